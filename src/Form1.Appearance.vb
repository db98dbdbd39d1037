' Styles the form's dashboard, games and settings pages at run time and animates a circular boost
' gauge in the hero panel. SetupBoostGauge wires the gauge's paint handler, the boost button's
' text changes, the option check boxes and a 30 ms timer. UpdateBoostGaugeTarget reads the button
' text to choose a target, BoostGaugeTimerTick eases Boost_Gauge_Value toward it, and
' DrawBoostGauge paints from that value. The usage bars hide three progress bars behind pairs of
' background and fill panels that UpdateUsageBar resizes from percentages. Many helpers size a
' label from its Parent's ClientSize, so each label must already have a sized parent.
Imports System.Drawing.Drawing2D

Partial Public Class Form1

  ''' <summary>
  ''' Places and styles the dashboard labels, check boxes and start button with fixed coordinates.
  ''' Widths derived from Parent.ClientSize throw a NullReferenceException if a label has no parent
  ''' yet.
  ''' </summary>
  Private Sub SetupDashboardText()

    ' vbCrLf splits the title over two lines, and AutoSize False keeps the fixed 290 by 68 box set
    ' below.
    Hero_Title_Label.Text = "Boost your PC" & vbCrLf & "for gaming"
    Hero_Title_Label.Font = New Font("Segoe UI Semibold", 17.0!, FontStyle.Bold)
    Hero_Title_Label.ForeColor = Color.White
    Hero_Title_Label.AutoSize = False
    Hero_Title_Label.Location = New Point(24, 2)
    Hero_Title_Label.Size = New Size(290, 68)
    Hero_Title_Label.TextAlign = ContentAlignment.TopLeft
    ' Compatible rendering draws this label with GDI+ (Graphics.DrawString) rather than GDI text
    ' rendering.
    Hero_Title_Label.UseCompatibleTextRendering = True

    Hero_Description_Label.Text = "Free up resources and apply safe gaming optimisations with one click."
    Hero_Description_Label.Font = New Font("Segoe UI", 9.0!, FontStyle.Regular)
    Hero_Description_Label.ForeColor = Color.FromArgb(175, 188, 205)
    Hero_Description_Label.AutoSize = False
    Hero_Description_Label.Location = New Point(24, 70)
    Hero_Description_Label.Size = New Size(286, 34)
    Hero_Description_Label.TextAlign = ContentAlignment.TopLeft

    Current_Power_Plan_Label.Font = New Font("Segoe UI", 8.5!, FontStyle.Regular)
    Current_Power_Plan_Label.ForeColor = Color.FromArgb(135, 155, 180)
    Current_Power_Plan_Label.AutoSize = False
    Current_Power_Plan_Label.Location = New Point(24, 103)
    Current_Power_Plan_Label.Size = New Size(290, 20)
    Current_Power_Plan_Label.TextAlign = ContentAlignment.MiddleLeft

    Boost_Status_Label.Font = New Font("Segoe UI Semibold", 8.5!, FontStyle.Bold)
    Boost_Status_Label.ForeColor = Color.FromArgb(80, 235, 120)
    Boost_Status_Label.AutoSize = False
    Boost_Status_Label.Location = New Point(24, 122)
    Boost_Status_Label.Size = New Size(290, 20)
    Boost_Status_Label.TextAlign = ContentAlignment.MiddleLeft

    ' The four option boxes stack 36 pixels apart, at tops 52, 88, 124 and 160.
    Boost_Clear_RAM_CheckBox.Text = "Free up RAM"
    Boost_Clear_RAM_CheckBox.Location = New Point(20, 52)
    Boost_Clear_RAM_CheckBox.Size = New Size(340, 24)

    Boost_High_Performance_CheckBox.Location = New Point(20, 88)
    Boost_High_Performance_CheckBox.Size = New Size(340, 24)

    Boost_Game_Mode_CheckBox.Location = New Point(20, 124)
    Boost_Game_Mode_CheckBox.Size = New Size(340, 24)

    Boost_Lower_Background_Priority_CheckBox.Location = New Point(20, 160)
    Boost_Lower_Background_Priority_CheckBox.Size = New Size(340, 24)

    ' The button's top of 144 falls just below the status label, which ends at 122 + 20 = 142.
    Start_Game_Boost_Button.Location = New Point(24, 144)
    Start_Game_Boost_Button.Size = New Size(220, 40)

    ' Raising the title in the z-order draws any sibling that overlaps its box beneath it.
    Hero_Title_Label.BringToFront()

    StyleCardHeading(CPU_Title_Label)
    StyleCardHeading(RAM_Title_Label)
    StyleCardHeading(Available_RAM_Title_Label)

    CPU_Title_Label.Text = "CPU USAGE"
    RAM_Title_Label.Text = "RAM USAGE"
    Available_RAM_Title_Label.Text = "AVAILABLE RAM"

    ' Leaves 32 pixels of the card's client width, the same amount SetupCardValue takes, so each
    ' heading and its value share a width; a 200-pixel card gives 168.
    CPU_Title_Label.Width = CPU_Title_Label.Parent.ClientSize.Width - 32
    RAM_Title_Label.Width = RAM_Title_Label.Parent.ClientSize.Width - 32
    Available_RAM_Title_Label.Width = Available_RAM_Title_Label.Parent.ClientSize.Width - 32

    SetupCardValue(CPU_Usage_Value_Label, 17.0!)
    SetupCardValue(RAM_Usage_Value_Label, 13.0!)
    SetupCardValue(Available_RAM_Value_Label, 16.0!)

    StylePanelHeading(Boost_Options_Title_Label)
    StylePanelHeading(Last_Boost_Title_Label)
    StylePanelHeading(Auto_Boost_Title_Label)

    Boost_Options_Title_Label.Text = "Boost Options"
    Last_Boost_Title_Label.Text = "Last Boost"
    Auto_Boost_Title_Label.Text = "Automatic Game Boost"

    ' The automatic boost heading leaves 50 more pixels free on the right than the other two
    ' headings.
    Boost_Options_Title_Label.Width = Boost_Options_Title_Label.Parent.ClientSize.Width - 40
    Last_Boost_Title_Label.Width = Last_Boost_Title_Label.Parent.ClientSize.Width - 40
    Auto_Boost_Title_Label.Width = Auto_Boost_Title_Label.Parent.ClientSize.Width - 90

    ' SetupInformationLabel works out each width from the label's current Left, so these labels'
    ' positions must already be set.
    SetupInformationLabel(Last_Boost_Time_Label, 8.5!, FontStyle.Regular, Color.FromArgb(135, 155, 180))
    SetupInformationLabel(Last_Memory_Freed_Label, 10.0!, FontStyle.Bold, Color.FromArgb(80, 235, 120))
    SetupInformationLabel(Last_Apps_Optimised_Label, 9.5!, FontStyle.Bold, Color.FromArgb(70, 170, 255))
    SetupInformationLabel(Last_Actions_Label, 9.5!, FontStyle.Bold, Color.FromArgb(180, 130, 255))

    SetupInformationLabel(Auto_Boost_Status_Label, 8.0!, FontStyle.Bold, Color.FromArgb(255, 185, 60))
    SetupInformationLabel(Auto_Boost_Games_Label, 9.0!, FontStyle.Regular, Color.FromArgb(175, 188, 205))

    Auto_Boost_Pro_Label.BackColor = Color.FromArgb(54, 38, 8)
    Auto_Boost_Pro_Label.ForeColor = Color.FromArgb(255, 190, 60)
    Auto_Boost_Pro_Label.TextAlign = ContentAlignment.MiddleCenter
    Auto_Boost_Pro_Label.Font = New Font("Segoe UI Semibold", 8.0!, FontStyle.Bold)
    Auto_Boost_Pro_Label.AutoSize = False

    Boost_Lower_Priority_Pro_Label.BackColor = Color.FromArgb(54, 38, 8)
    Boost_Lower_Priority_Pro_Label.ForeColor = Color.FromArgb(255, 190, 60)
    Boost_Lower_Priority_Pro_Label.TextAlign = ContentAlignment.MiddleCenter
    Boost_Lower_Priority_Pro_Label.Font = New Font("Segoe UI Semibold", 8.0!, FontStyle.Bold)
    Boost_Lower_Priority_Pro_Label.AutoSize = False

    Boost_Clear_RAM_Pro_Label.Font = New Font("Segoe UI", 8.0!, FontStyle.Regular)
    Boost_Clear_RAM_Pro_Label.ForeColor = Color.FromArgb(255, 190, 60)
    Boost_Clear_RAM_Pro_Label.AutoSize = False

    If Boost_Clear_RAM_Pro_Label.Height < 20 Then
      Boost_Clear_RAM_Pro_Label.Height = 20
    End If

    ' The badge and the note go beside the check boxes they belong to, which were moved above.
    Boost_Lower_Priority_Pro_Label.Top = Boost_Lower_Background_Priority_CheckBox.Top + 2
    ' The note starts at x 150, two pixels below the check box top, and its width leaves a
    ' 20-pixel right margin: a 400-pixel panel gives a width of 230, ending at 380.
    Boost_Clear_RAM_Pro_Label.SetBounds(150, Boost_Clear_RAM_CheckBox.Top + 2, Boost_Options_Panel.ClientSize.Width - 170, 20)

  End Sub

  ''' <summary>
  ''' Turns the hero picture box into a painted gauge and connects everything that moves it. The
  ''' designer image is cleared so that only DrawBoostGauge's drawing shows.
  ''' </summary>
  Private Sub SetupBoostGauge()

    Hero_Image_PictureBox.Image = Nothing
    Hero_Image_PictureBox.SizeMode = PictureBoxSizeMode.Normal
    Hero_Image_PictureBox.BackColor = Color.Transparent
    Hero_Image_PictureBox.Size = New Size(165, 165)
    ' A 165-pixel box at client width minus 176 ends 11 pixels from the hero panel's right edge.
    Hero_Image_PictureBox.Location = New Point(Hero_Panel.ClientSize.Width - 176, 12)
    Hero_Image_PictureBox.Region = Nothing

    AddHandler Hero_Image_PictureBox.Paint, AddressOf DrawBoostGauge
    ' The button's text is how the boost state is read, so every text change recomputes the
    ' target.
    AddHandler Start_Game_Boost_Button.TextChanged, AddressOf BoostButtonTextChanged
    ' Option changes only repaint. The target is recomputed only from the button text, so ticking
    ' a box during a boost does not move the needle.
    AddHandler Boost_Clear_RAM_CheckBox.CheckedChanged, AddressOf BoostGaugeOptionChanged
    AddHandler Boost_High_Performance_CheckBox.CheckedChanged, AddressOf BoostGaugeOptionChanged
    AddHandler Boost_Game_Mode_CheckBox.CheckedChanged, AddressOf BoostGaugeOptionChanged
    AddHandler Boost_Lower_Background_Priority_CheckBox.CheckedChanged, AddressOf BoostGaugeOptionChanged
    AddHandler Me.FormClosed, AddressOf DisposeBoostGauge

    ' Tick is the Windows Forms timer event, so the animation steps run on the UI thread about 33
    ' times a second.
    Boost_Gauge_Timer = New Timer()
    Boost_Gauge_Timer.Interval = 30
    AddHandler Boost_Gauge_Timer.Tick, AddressOf BoostGaugeTimerTick

    ' Sets the first target from the current button text and starts the timer.
    UpdateBoostGaugeTarget()

  End Sub

  Private Sub BoostButtonTextChanged(sender As Object, e As EventArgs)
    UpdateBoostGaugeTarget()
  End Sub

  Private Sub BoostGaugeOptionChanged(sender As Object, e As EventArgs)
    Hero_Image_PictureBox.Invalidate()
  End Sub

  ''' <summary>
  ''' Chooses the needle's target from the button text, trimmed and compared in upper case, so "
  ''' Stop Game Boost" also matches. "BOOSTING..." resets the action count and captures a new target
  ''' from the checked options. "STOP GAME BOOST" keeps the target captured at that start. Any other
  ''' text sends the needle back to 0.
  ''' </summary>
  Private Sub UpdateBoostGaugeTarget()

    Dim ButtonState As String = Start_Game_Boost_Button.Text.Trim().ToUpperInvariant()

    If ButtonState = "BOOSTING..." Then
      Boost_Gauge_Actions_Applied = 0
      Boost_Gauge_Active_Options = GetSelectedBoostOptionCount()
      Boost_Gauge_Active_Target = GetBoostGaugeTarget(Boost_Gauge_Active_Options)
      Boost_Gauge_Target = Boost_Gauge_Active_Target
    ElseIf ButtonState = "STOP GAME BOOST" Then
      ' Uses the stored active target instead of recounting, so the needle holds where the boost
      ' began.
      Boost_Gauge_Target = Boost_Gauge_Active_Target
    Else
      Boost_Gauge_Target = 0.0F
    End If

    ' The guard skips a timer set to Nothing by DisposeBoostGauge after the form closes, and
    ' starts a stopped one so the needle animates toward the new target.
    If Boost_Gauge_Timer IsNot Nothing AndAlso Not Boost_Gauge_Timer.Enabled Then
      Boost_Gauge_Timer.Start()
    End If

  End Sub

  ''' <summary>
  ''' Returns 0 to 4. The background priority option counts only while
  ''' GlobalVariables.GlobalActivatePro is True, so a checked but locked option adds nothing.
  ''' </summary>
  Private Function GetSelectedBoostOptionCount() As Integer

    Dim SelectedOptions As Integer = 0

    If Boost_Clear_RAM_CheckBox.Checked Then SelectedOptions += 1
    If Boost_High_Performance_CheckBox.Checked Then SelectedOptions += 1
    If Boost_Game_Mode_CheckBox.Checked Then SelectedOptions += 1
    If Boost_Lower_Background_Priority_CheckBox.Checked AndAlso GlobalVariables.GlobalActivatePro Then SelectedOptions += 1

    Return SelectedOptions

  End Function

  ''' <summary>
  ''' Maps the option count to a gauge percentage: two options give 55. A count of 0, or anything
  ''' outside 1 to 4, gives 0.
  ''' </summary>
  Private Function GetBoostGaugeTarget(ByVal SelectedOptions As Integer) As Single

    Select Case SelectedOptions
      Case 1
        Return 35.0F
      Case 2
        Return 55.0F
      Case 3
        Return 75.0F
      Case 4
        Return 92.0F
      Case Else
        Return 0.0F
    End Select

  End Function

  ''' <summary>
  ''' Eases the value toward the target without overshooting. It climbs by at most 1.25 a tick and
  ''' falls by at most 1.8. Within 0.6 it snaps to the target and stops the timer. From 0 to 55, 44
  ''' steps of 1.25 land exactly on 55, and the 45th tick snaps and stops: about 1.35 s at 30 ms.
  ''' Falling from 55, 30 steps reach 1.0, a final step of 1.0 reaches 0, and the next tick stops.
  ''' </summary>
  Private Sub BoostGaugeTimerTick(sender As Object, e As EventArgs)

    Dim Difference As Single = Boost_Gauge_Target - Boost_Gauge_Value

    If Math.Abs(Difference) < 0.6F Then
      Boost_Gauge_Value = Boost_Gauge_Target
      Boost_Gauge_Timer.Stop()
    ElseIf Difference > 0.0F Then
      Boost_Gauge_Value += Math.Min(1.25F, Difference)
    Else
      Boost_Gauge_Value += Math.Max(-1.8F, Difference)
    End If

    Hero_Image_PictureBox.Invalidate()

  End Sub

  ''' <summary>
  ''' Paints the gauge from Boost_Gauge_Value alone, plus the button text for the action count. A
  ''' 165 by 165 client area gives a centre of (82.5, 90.75) and a radius of 61.05. The centre sits
  ''' at 55 % of the height to leave room for the count text below it.
  ''' </summary>
  Private Sub DrawBoostGauge(sender As Object, e As PaintEventArgs)

    e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
    e.Graphics.PixelOffsetMode = PixelOffsetMode.HighQuality

    Dim Centre_X As Single = Hero_Image_PictureBox.ClientSize.Width / 2.0F
    Dim Centre_Y As Single = Hero_Image_PictureBox.ClientSize.Height * 0.55F
    Dim Radius As Single = Math.Min(Hero_Image_PictureBox.ClientSize.Width, Hero_Image_PictureBox.ClientSize.Height) * 0.37F

    ' GDI+ measures angles clockwise from the positive x axis. Starting at 135° and sweeping 270°
    ' runs from lower left over the top to lower right, leaving the bottom quarter open.
    Dim GaugeRectangle As New RectangleF(Centre_X - Radius, Centre_Y - Radius, Radius * 2.0F, Radius * 2.0F)
    ' A faint track ring sits 13 pixels inside the segmented arc.
    Dim InnerRadius As Single = Radius - 13.0F
    Dim InnerRectangle As New RectangleF(Centre_X - InnerRadius, Centre_Y - InnerRadius, InnerRadius * 2.0F, InnerRadius * 2.0F)

    Using FaintGaugeTrack As New Pen(Color.FromArgb(25, 43, 67), 1.5F)
      e.Graphics.DrawArc(FaintGaugeTrack, InnerRectangle, 135.0F, 270.0F)
    End Using

    ' Each of the 24 segments covers 11.25° but is drawn 3.2° shorter, which leaves the gaps
    ' between them.
    Dim SegmentCount As Integer = 24
    Dim SegmentSweepAngle As Single = 270.0F / SegmentCount
    Dim SegmentDrawAngle As Single = SegmentSweepAngle - 3.2F
    ' Rounds up, so any part of a segment lights it: 55 gives 13.2, so 14 segments; 92 gives 23; 0
    ' gives none.
    Dim FilledSegments As Integer = CInt(Math.Ceiling((Boost_Gauge_Value / 100.0F) * SegmentCount))

    For SegmentIndex As Integer = 0 To SegmentCount - 1

      Dim SegmentStartAngle As Single = 135.0F + (SegmentIndex * SegmentSweepAngle)

      ' Every segment is first drawn in the inactive colour, and filled segments are drawn over
      ' it.
      Using InactiveSegmentPen As New Pen(Color.FromArgb(29, 49, 74), 7.0F)
        InactiveSegmentPen.StartCap = LineCap.Flat
        InactiveSegmentPen.EndCap = LineCap.Flat
        e.Graphics.DrawArc(InactiveSegmentPen, GaugeRectangle, SegmentStartAngle, SegmentDrawAngle)
      End Using

      If SegmentIndex < FilledSegments Then

        ' Position runs from 0 at the first segment to 1 at the last. Indices 0 to 14 are blue
        ' (14/23 ≈ 0.61), 15 to 19 purple (19/23 ≈ 0.83) and 20 to 23 red. At 92, segments 0 to 22
        ' fill, so three of them are red.
        Dim SegmentPosition As Single = CSng(SegmentIndex) / CSng(SegmentCount - 1)
        Dim SegmentColour As Color

        If SegmentPosition < 0.65F Then
          SegmentColour = Color.FromArgb(0, 164, 254)
        ElseIf SegmentPosition < 0.84F Then
          SegmentColour = Color.FromArgb(124, 58, 237)
        Else
          SegmentColour = Color.FromArgb(239, 68, 100)
        End If

        ' A wider, mostly transparent pen in the same colour is drawn first, so it shows as a glow
        ' around the 7-pixel segment.
        Using SegmentGlowPen As New Pen(Color.FromArgb(55, SegmentColour), 12.0F)
          SegmentGlowPen.StartCap = LineCap.Flat
          SegmentGlowPen.EndCap = LineCap.Flat
          e.Graphics.DrawArc(SegmentGlowPen, GaugeRectangle, SegmentStartAngle, SegmentDrawAngle)
        End Using

        Using SegmentPen As New Pen(SegmentColour, 7.0F)
          SegmentPen.StartCap = LineCap.Flat
          SegmentPen.EndCap = LineCap.Flat
          e.Graphics.DrawArc(SegmentPen, GaugeRectangle, SegmentStartAngle, SegmentDrawAngle)
        End Using

      End If

    Next

    ' Draws 13 ticks, 22.5° apart, standing for 0, 8.33 … 100. Each tick runs out to Radius + 10.
    ' Every third tick (0, 25, 50, 75, 100) starts at Radius + 3 instead of Radius + 5, so it is
    ' longer and thicker. A tick lights once the value reaches its own value.
    For TickIndex As Integer = 0 To 12

      Dim TickAngleDegrees As Single = 135.0F + ((TickIndex / 12.0F) * 270.0F)
      Dim TickAngleRadians As Double = TickAngleDegrees * Math.PI / 180.0
      Dim TickInnerRadius As Single = Radius + 10.0F
      Dim TickOuterRadius As Single = Radius + (If(TickIndex Mod 3 = 0, 3.0F, 5.0F))
      Dim TickInnerPoint As New PointF(CSng(Centre_X + Math.Cos(TickAngleRadians) * TickInnerRadius), CSng(Centre_Y + Math.Sin(TickAngleRadians) * TickInnerRadius))
      Dim TickOuterPoint As New PointF(CSng(Centre_X + Math.Cos(TickAngleRadians) * TickOuterRadius), CSng(Centre_Y + Math.Sin(TickAngleRadians) * TickOuterRadius))
      Dim TickValue As Single = (TickIndex / 12.0F) * 100.0F
      Dim TickColour As Color = If(Boost_Gauge_Value >= TickValue, Color.FromArgb(105, 195, 255), Color.FromArgb(57, 76, 101))

      Using TickPen As New Pen(TickColour, If(TickIndex Mod 3 = 0, 1.8F, 1.0F))
        e.Graphics.DrawLine(TickPen, TickOuterPoint, TickInnerPoint)
      End Using

    Next

    ' Uses the same mapping as the arc: 0 points to 135°, 50 points straight up at 270°, and 100
    ' points to 405°, the same as 45°. The needle stops 19 pixels short of the arc radius and
    ' turns red at 84 or more.
    Dim NeedleAngle As Double = (135.0F + ((Boost_Gauge_Value / 100.0F) * 270.0F)) * Math.PI / 180.0
    Dim NeedleRadius As Single = Radius - 19.0F
    Dim NeedlePoint As New PointF(CSng(Centre_X + Math.Cos(NeedleAngle) * NeedleRadius), CSng(Centre_Y + Math.Sin(NeedleAngle) * NeedleRadius))
    Dim NeedleColour As Color = If(Boost_Gauge_Value >= 84.0F, Color.FromArgb(245, 85, 75), Color.FromArgb(0, 164, 254))

    Using NeedleGlowPen As New Pen(Color.FromArgb(70, NeedleColour), 9.0F)
      NeedleGlowPen.StartCap = LineCap.Round
      NeedleGlowPen.EndCap = LineCap.Round
      e.Graphics.DrawLine(NeedleGlowPen, New PointF(Centre_X, Centre_Y), NeedlePoint)
    End Using

    Using NeedlePen As New Pen(NeedleColour, 3.0F)
      NeedlePen.StartCap = LineCap.Round
      NeedlePen.EndCap = LineCap.Round
      e.Graphics.DrawLine(NeedlePen, New PointF(Centre_X, Centre_Y), NeedlePoint)
    End Using

    ' The hub is painted after the needle, so it covers the needle's base at the centre.
    Using HubBrush As New SolidBrush(Color.FromArgb(7, 18, 34))
      e.Graphics.FillEllipse(HubBrush, Centre_X - 7.0F, Centre_Y - 7.0F, 14.0F, 14.0F)
    End Using

    Using HubPen As New Pen(Color.FromArgb(0, 145, 255), 2.0F)
      e.Graphics.DrawEllipse(HubPen, Centre_X - 7.0F, Centre_Y - 7.0F, 14.0F, 14.0F)
    End Using

    Dim ButtonState As String = Start_Game_Boost_Button.Text.Trim().ToUpperInvariant()
    Dim DisplayedActionCount As Integer = 0

    ' Outside the stop state the count stays 0, so "0/4" shows both while boosting and while idle.
    If ButtonState = "STOP GAME BOOST" Then
      DisplayedActionCount = Boost_Gauge_Actions_Applied
    End If

    Using ActionCountFont As New Font("Segoe UI Semibold", 10.0F, FontStyle.Bold)
      Using ActionLabelFont As New Font("Segoe UI Semibold", 6.5F, FontStyle.Bold)
        Using StringFormat As New StringFormat()
          StringFormat.Alignment = StringAlignment.Center
          StringFormat.LineAlignment = StringAlignment.Center
          Using CountBrush As New SolidBrush(Color.White)
            ' The count sits 13 pixels below the centre and the "ACTIONS" caption 29 pixels below
            ' it, both centred in their rectangles.
            e.Graphics.DrawString($"{DisplayedActionCount}/4", ActionCountFont, CountBrush,
                    New RectangleF(Centre_X - 30.0F, Centre_Y + 13.0F, 60.0F, 18.0F), StringFormat)
          End Using
          Using ActionBrush As New SolidBrush(Color.FromArgb(115, 160, 205))
            e.Graphics.DrawString("ACTIONS", ActionLabelFont, ActionBrush,
                    New RectangleF(Centre_X - 35.0F, Centre_Y + 29.0F, 70.0F, 14.0F), StringFormat)
          End Using
        End Using
      End Using
    End Using

  End Sub

  ''' <summary>
  ''' Clamps to 0 to 4, so 6 is shown as 4 and −1 as 0, then repaints. The count appears only while
  ''' the button reads "STOP GAME BOOST".
  ''' </summary>
  Private Sub UpdateBoostGaugeActions(ByVal ActionsApplied As Integer)

    Boost_Gauge_Actions_Applied = Math.Max(0, Math.Min(4, ActionsApplied))
    Hero_Image_PictureBox.Invalidate()

  End Sub

  ''' <summary>
  ''' Stops and frees the timer when the form closes. The Nothing it leaves makes
  ''' UpdateBoostGaugeTarget skip starting it again.
  ''' </summary>
  Private Sub DisposeBoostGauge(sender As Object, e As FormClosedEventArgs)

    If Boost_Gauge_Timer IsNot Nothing Then
      Boost_Gauge_Timer.Stop()
      Boost_Gauge_Timer.Dispose()
      Boost_Gauge_Timer = Nothing
    End If

  End Sub

  ''' <summary>
  ''' Sets only the height. Callers set each card heading's width from its parent afterwards.
  ''' </summary>
  Private Sub StyleCardHeading(ByVal TargetLabel As Label)

    TargetLabel.Font = New Font("Segoe UI Semibold", 9.0!, FontStyle.Bold)
    TargetLabel.ForeColor = Color.FromArgb(155, 175, 200)
    TargetLabel.AutoSize = False
    TargetLabel.Height = 22
    TargetLabel.TextAlign = ContentAlignment.MiddleLeft

  End Sub

  ''' <summary>
  ''' Needs the label's Parent set, because the width is the parent's client width less 32; the
  ''' height is fixed at 38.
  ''' </summary>
  Private Sub SetupCardValue(ByVal TargetLabel As Label, ByVal FontSize As Single)

    TargetLabel.Font = New Font("Segoe UI Semibold", FontSize, FontStyle.Bold)
    TargetLabel.ForeColor = Color.White
    TargetLabel.AutoSize = False
    TargetLabel.Size = New Size(TargetLabel.Parent.ClientSize.Width - 32, 38)
    TargetLabel.TextAlign = ContentAlignment.MiddleLeft

  End Sub

  Private Sub SetupInformationLabel(ByVal TargetLabel As Label, ByVal FontSize As Single, ByVal TargetStyle As FontStyle, ByVal TextColour As Color)

    ' Bold text switches to the Semibold face, so Bold applies on top of an already heavier font.
    Dim FontName As String = If(TargetStyle = FontStyle.Bold, "Segoe UI Semibold", "Segoe UI")
    TargetLabel.Font = New Font(FontName, FontSize, TargetStyle)
    TargetLabel.ForeColor = TextColour
    TargetLabel.AutoSize = False
    TargetLabel.Height = 24
    ' The label spans its parent, leaving the same margin on the right as on the left, so a longer
    ' text than the designer's is not cut off. Like SetupCardValue, it needs the parent set.
    TargetLabel.Width = TargetLabel.Parent.ClientSize.Width - TargetLabel.Left * 2
    ' With a 300-pixel parent and a Left of 20, the width becomes 260.
    TargetLabel.TextAlign = ContentAlignment.MiddleLeft

  End Sub

  Private Sub StylePanelHeading(ByVal TargetLabel As Label)

    TargetLabel.Font = New Font("Segoe UI Semibold", 11.0!, FontStyle.Bold)
    TargetLabel.ForeColor = Color.White
    TargetLabel.AutoSize = False
    TargetLabel.Height = 26
    TargetLabel.TextAlign = ContentAlignment.MiddleLeft

  End Sub

  ''' <summary>
  ''' Applies the shared dark card colour and rounds the corners with a 14-pixel radius.
  ''' </summary>
  Private Sub StylePanel(ByVal PanelControl As Panel)

    PanelControl.BackColor = Color.FromArgb(14, 24, 40)
    PanelControl.BorderStyle = BorderStyle.None
    RoundControl(PanelControl, 14)

  End Sub

  ''' <summary>
  ''' Clips the control to a rectangle whose corners are quarter circles of the given radius. Like
  ''' RemoveTabControlBorder's, the region does not follow later resizes.
  ''' </summary>
  Private Sub RoundControl(ByVal TargetControl As Control, ByVal Radius As Integer)

    ' The four corner arcs run clockwise from top left. GraphicsPath joins consecutive arcs with
    ' straight edges, and CloseFigure adds the last edge back to the start. A 200 by 100 control
    ' with radius 14 puts 28-pixel arcs at (0,0), (172,0), (172,72) and (0,72).
    Dim Diameter As Integer = Radius * 2

    Using RoundedPath As New GraphicsPath()
      RoundedPath.AddArc(0, 0, Diameter, Diameter, 180.0F, 90.0F)
      RoundedPath.AddArc(TargetControl.Width - Diameter, 0, Diameter, Diameter, 270.0F, 90.0F)
      RoundedPath.AddArc(TargetControl.Width - Diameter, TargetControl.Height - Diameter, Diameter, Diameter, 0.0F, 90.0F)
      RoundedPath.AddArc(0, TargetControl.Height - Diameter, Diameter, Diameter, 90.0F, 90.0F)
      RoundedPath.CloseFigure()
      TargetControl.Region = New Region(RoundedPath)
    End Using

  End Sub

  ''' <summary>
  ''' Assigning Region = Nothing in this and the other button styles clears any earlier clipping,
  ''' such as one from RoundControl, so each button keeps its full rectangle.
  ''' </summary>
  Private Sub StyleNavigationButton(ByVal NavigationButton As Button)

    NavigationButton.FlatStyle = FlatStyle.Flat
    NavigationButton.FlatAppearance.BorderSize = 0
    NavigationButton.FlatAppearance.MouseOverBackColor = Color.FromArgb(19, 53, 93)
    NavigationButton.FlatAppearance.MouseDownBackColor = Color.FromArgb(11, 70, 145)
    NavigationButton.BackColor = Color.FromArgb(10, 18, 31)
    NavigationButton.ForeColor = Color.FromArgb(225, 232, 242)
    NavigationButton.Font = New Font("Segoe UI Semibold", 10.0!, FontStyle.Bold)
    NavigationButton.TextAlign = ContentAlignment.MiddleCenter
    NavigationButton.Cursor = Cursors.Hand
    NavigationButton.Region = Nothing

  End Sub

  Private Sub StyleMainButton(ByVal MainButton As Button)

    MainButton.FlatStyle = FlatStyle.Flat
    MainButton.FlatAppearance.BorderSize = 0
    MainButton.FlatAppearance.MouseOverBackColor = Color.FromArgb(28, 126, 255)
    MainButton.FlatAppearance.MouseDownBackColor = Color.FromArgb(0, 82, 205)
    MainButton.BackColor = Color.FromArgb(0, 104, 255)
    MainButton.ForeColor = Color.White
    MainButton.Font = New Font("Segoe UI Semibold", 10.0!, FontStyle.Bold)
    MainButton.TextAlign = ContentAlignment.MiddleCenter
    MainButton.Cursor = Cursors.Hand
    MainButton.Region = Nothing

  End Sub

  Private Sub StyleDarkButton(ByVal DarkButton As Button)

    DarkButton.FlatStyle = FlatStyle.Flat
    DarkButton.FlatAppearance.BorderSize = 1
    DarkButton.FlatAppearance.BorderColor = Color.FromArgb(45, 61, 82)
    DarkButton.FlatAppearance.MouseOverBackColor = Color.FromArgb(29, 44, 66)
    DarkButton.FlatAppearance.MouseDownBackColor = Color.FromArgb(36, 56, 84)
    DarkButton.BackColor = Color.FromArgb(20, 31, 49)
    DarkButton.ForeColor = Color.White
    DarkButton.Font = New Font("Segoe UI Semibold", 9.0!, FontStyle.Bold)
    DarkButton.TextAlign = ContentAlignment.MiddleCenter
    DarkButton.Cursor = Cursors.Hand
    DarkButton.Region = Nothing

  End Sub

  Private Sub StyleWindowButton(ByVal WindowButton As Button)

    WindowButton.FlatStyle = FlatStyle.Flat
    WindowButton.FlatAppearance.BorderSize = 0
    WindowButton.BackColor = Color.FromArgb(18, 28, 43)
    WindowButton.ForeColor = Color.FromArgb(190, 202, 218)
    WindowButton.Font = New Font("Segoe UI", 10.0!, FontStyle.Bold)
    WindowButton.TextAlign = ContentAlignment.MiddleCenter
    WindowButton.Cursor = Cursors.Hand
    WindowButton.Region = Nothing

  End Sub

  ''' <summary>
  ''' Returns the three page buttons to the background StyleNavigationButton gives them, then
  ''' highlights the chosen one. The order matters: if the highlight came first, resetting the
  ''' chosen button would remove it.
  ''' </summary>
  Private Sub SelectNavigationButton(ByVal SelectedButton As Button)

    Dashboard_Button.BackColor = Color.FromArgb(10, 18, 31)
    My_Games_Button.BackColor = Color.FromArgb(10, 18, 31)
    Settings_Button.BackColor = Color.FromArgb(10, 18, 31)

    SelectedButton.BackColor = Color.FromArgb(16, 73, 139)

  End Sub

  ''' <summary>
  ''' Gives one shared look to the check boxes on all three pages.
  ''' </summary>
  Private Sub SetupCheckBoxAppearance()

    StyleCheckBox(Boost_Clear_RAM_CheckBox)
    StyleCheckBox(Boost_High_Performance_CheckBox)
    StyleCheckBox(Boost_Game_Mode_CheckBox)
    StyleCheckBox(Boost_Lower_Background_Priority_CheckBox)
    StyleCheckBox(My_Games_Auto_Boost_CheckBox)
    StyleCheckBox(My_Games_Restore_CheckBox)
    StyleCheckBox(Settings_Start_With_Windows_CheckBox)
    StyleCheckBox(Settings_Start_Minimised_CheckBox)
    StyleCheckBox(Settings_Minimise_To_Tray_CheckBox)
    StyleCheckBox(Settings_Show_Notifications_CheckBox)

  End Sub

  Private Sub StyleCheckBox(ByVal TargetCheckBox As CheckBox)

    TargetCheckBox.ForeColor = Color.FromArgb(225, 232, 242)
    TargetCheckBox.Font = New Font("Segoe UI", 9.5!, FontStyle.Regular)
    TargetCheckBox.FlatStyle = FlatStyle.Flat
    TargetCheckBox.AutoSize = False

    ' Heights below 24 are raised to 24, and taller boxes keep their height.
    If TargetCheckBox.Height < 24 Then
      TargetCheckBox.Height = 24
    End If

    TargetCheckBox.TextAlign = ContentAlignment.MiddleLeft
    TargetCheckBox.Cursor = Cursors.Hand
    ' Turning off the visual-style back colour lets the form's own BackColor show behind the flat
    ' check box.
    TargetCheckBox.UseVisualStyleBackColor = False

  End Sub

  Private Sub SetupGamesList()

    My_Games_ListView.View = View.Details
    My_Games_ListView.FullRowSelect = True
    My_Games_ListView.MultiSelect = False
    My_Games_ListView.SmallImageList = My_Games_ImageList
    My_Games_ListView.BackColor = Color.FromArgb(14, 24, 40)
    My_Games_ListView.ForeColor = Color.FromArgb(225, 232, 242)
    My_Games_ListView.BorderStyle = BorderStyle.None
    My_Games_ListView.Font = New Font("Segoe UI", 9.5!, FontStyle.Regular)

    ' The path column takes the rest of the width.
    My_Games_ListView.Columns.Clear()
    My_Games_ListView.Columns.Add("Game", 240)
    ' The name column takes 240 pixels plus a 4-pixel allowance, so a 700-pixel list gives the
    ' path column 456.
    My_Games_ListView.Columns.Add("Location", My_Games_ListView.ClientSize.Width - 244)

    My_Games_Auto_Boost_CheckBox.Width = 380
    My_Games_Restore_CheckBox.Width = 380

  End Sub

  ''' <summary>
  ''' The panel covers the list while it is empty. RefreshGamesList shows and hides it.
  ''' </summary>
  Private Sub SetupGamesEmptyState()

    ' Copies the list's bounds in parent coordinates, so the overlay lines up only when the list
    ' sits directly on the tab page.
    My_Games_Empty_Panel = New Panel()
    My_Games_Empty_Panel.Parent = My_Games_TabPage
    My_Games_Empty_Panel.Bounds = My_Games_ListView.Bounds
    My_Games_Empty_Panel.BackColor = My_Games_ListView.BackColor

    My_Games_Empty_Title_Label = New Label()
    My_Games_Empty_Title_Label.Parent = My_Games_Empty_Panel
    StylePanelHeading(My_Games_Empty_Title_Label)
    My_Games_Empty_Title_Label.Text = "No games added yet"
    My_Games_Empty_Title_Label.TextAlign = ContentAlignment.MiddleCenter
    My_Games_Empty_Title_Label.SetBounds(0, 110, My_Games_Empty_Panel.Width, 26)

    My_Games_Empty_Description_Label = New Label()
    My_Games_Empty_Description_Label.Parent = My_Games_Empty_Panel
    ' The parent is set before SetupInformationLabel runs, because it reads Parent.ClientSize; the
    ' SetBounds call below then replaces that width.
    SetupInformationLabel(My_Games_Empty_Description_Label, 9.0!, FontStyle.Regular, Color.FromArgb(175, 188, 205))
    My_Games_Empty_Description_Label.Text = "Add a game's .exe file and Game Boost can start by itself when the game does."
    My_Games_Empty_Description_Label.TextAlign = ContentAlignment.MiddleCenter
    My_Games_Empty_Description_Label.SetBounds(0, 142, My_Games_Empty_Panel.Width, 24)

    My_Games_Empty_Add_Button = New Button()
    My_Games_Empty_Add_Button.Parent = My_Games_Empty_Panel
    StyleMainButton(My_Games_Empty_Add_Button)
    ' Shares the text and click handler of Add_Game_Button, so both add games the same way. The
    ' handler receives this button as sender.
    My_Games_Empty_Add_Button.Text = Add_Game_Button.Text
    ' Integer division centres the 160-pixel button: a 700-pixel panel puts it at x 270.
    My_Games_Empty_Add_Button.SetBounds((My_Games_Empty_Panel.Width - 160) \ 2, 186, 160, 40)
    AddHandler My_Games_Empty_Add_Button.Click, AddressOf Add_Game_Button_Click

    ' Raises the panel above the list so the empty message covers it.
    My_Games_Empty_Panel.BringToFront()

  End Sub

  ''' <summary>
  ''' Styles the settings page, sizing each heading and check box from its container the same way as
  ''' the dashboard.
  ''' </summary>
  Private Sub SetupSettingsPage()

    For Each Heading As Label In {Settings_General_Title_Label, Activation_Title_Label, About_Title_Label}
      StylePanelHeading(Heading)
      Heading.Width = Heading.Parent.ClientSize.Width - 40
    Next

    For Each TextLabel As Label In {Activation_Description_Label, Activation_Email_Label, Activation_Product_Key_Label, Version_Label}
      SetupInformationLabel(TextLabel, 9.0!, FontStyle.Regular, Color.FromArgb(175, 188, 205))
    Next

    SetupInformationLabel(Activation_Result_Label, 9.0!, FontStyle.Bold, Color.FromArgb(70, 170, 255))
    SetupInformationLabel(New_Update_Label, 9.0!, FontStyle.Bold, Color.White)
    New_Update_Label.Cursor = Cursors.Hand

    ' These two end where their text boxes begin.
    Activation_Email_Label.Width = Activation_Email_TextBox.Left - Activation_Email_Label.Left
    Activation_Product_Key_Label.Width = Activation_Product_Key_TextBox.Left - Activation_Product_Key_Label.Left

    For Each InputBox As TextBox In {Activation_Email_TextBox, Activation_Product_Key_TextBox}
      InputBox.BackColor = Color.FromArgb(20, 31, 49)
      InputBox.ForeColor = Color.White
      InputBox.BorderStyle = BorderStyle.FixedSingle
    Next

    For Each SettingCheckBox As CheckBox In {Settings_Start_With_Windows_CheckBox, Settings_Start_Minimised_CheckBox, Settings_Minimise_To_Tray_CheckBox, Settings_Show_Notifications_CheckBox}
      ' Keeps equal left and right margins inside General_Settings_Panel, whatever the box's own
      ' parent.
      SettingCheckBox.Width = General_Settings_Panel.ClientSize.Width - SettingCheckBox.Left * 2
    Next

  End Sub

  ''' <summary>
  ''' Replaces each of the three progress bars with a custom-drawn bar in its own colour, storing
  ''' the new panels in the form's bar fields.
  ''' </summary>
  Private Sub SetupUsageBars()

    CreateUsageBar(CPU_Usage_ProgressBar, CPU_Bar_Background, CPU_Bar_Fill, Color.FromArgb(0, 130, 255))
    CreateUsageBar(RAM_Usage_ProgressBar, RAM_Bar_Background, RAM_Bar_Fill, Color.FromArgb(155, 70, 255))
    CreateUsageBar(Available_RAM_ProgressBar, Available_RAM_Bar_Background, Available_RAM_Bar_Fill, Color.FromArgb(45, 205, 110))

  End Sub

  ''' <summary>
  ''' ByRef lets the form's fields receive the new panels. Any earlier background panel is disposed
  ''' first, and its fill panel goes with it as a child, so a repeat call does not stack bars. The
  ''' hidden progress bar stays as the source of position and size.
  ''' </summary>
  Private Sub CreateUsageBar(ByVal OldProgressBar As ProgressBar, ByRef BackgroundPanel As Panel, ByRef FillPanel As Panel, ByVal FillColour As Color)

    If BackgroundPanel IsNot Nothing Then
      BackgroundPanel.Dispose()
    End If

    OldProgressBar.Visible = False

    BackgroundPanel = New Panel()
    BackgroundPanel.Parent = OldProgressBar.Parent
    BackgroundPanel.Location = OldProgressBar.Location
    BackgroundPanel.Size = OldProgressBar.Size
    BackgroundPanel.BackColor = Color.FromArgb(31, 44, 63)
    BackgroundPanel.BorderStyle = BorderStyle.None
    BackgroundPanel.Region = Nothing

    FillPanel = New Panel()
    FillPanel.Parent = BackgroundPanel
    FillPanel.Location = Point.Empty
    ' The fill starts as a 2-pixel sliver until UpdateUsageBar sets its real width.
    FillPanel.Size = New Size(2, BackgroundPanel.ClientSize.Height)
    FillPanel.BackColor = FillColour
    FillPanel.BorderStyle = BorderStyle.None
    FillPanel.Region = Nothing

    BackgroundPanel.BringToFront()

  End Sub

  Private Sub UpdateUsageBars(ByVal CPUValue As Integer, ByVal RAMValue As Integer, ByVal AvailableRAMValue As Integer)

    UpdateUsageBar(CPU_Bar_Background, CPU_Bar_Fill, CPUValue)
    UpdateUsageBar(RAM_Bar_Background, RAM_Bar_Fill, RAMValue)
    UpdateUsageBar(Available_RAM_Bar_Background, Available_RAM_Bar_Fill, AvailableRAMValue)

  End Sub

  ''' <summary>
  ''' Does nothing until SetupUsageBars has created the panels. Out-of-range input is clamped to 0
  ''' to 100, and 0 hides the fill entirely.
  ''' </summary>
  Private Sub UpdateUsageBar(ByVal BackgroundPanel As Panel, ByVal FillPanel As Panel, ByVal Percentage As Integer)

    If BackgroundPanel Is Nothing OrElse FillPanel Is Nothing Then
      Exit Sub
    End If

    Percentage = Math.Max(0, Math.Min(100, Percentage))

    If Percentage = 0 Then
      FillPanel.Visible = False
      Exit Sub
    End If

    FillPanel.Visible = True
    FillPanel.Location = Point.Empty
    ' The width is proportional with a floor of 2 pixels. For a 250-pixel bar at 37 %, 92.5
    ' becomes 92 because CInt rounds halves to even.
    FillPanel.Width = Math.Max(2, CInt(BackgroundPanel.ClientSize.Width * Percentage / 100.0))
    FillPanel.Height = BackgroundPanel.ClientSize.Height
    FillPanel.Region = Nothing

  End Sub

End Class
