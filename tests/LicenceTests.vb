''' <summary>
''' Tests Pro activation and how the licence state shows across the window. Where a test needs the
''' free state it sets GlobalVariables.AllFeaturesFree to False, so the outcome rests on the licence
''' check alone. That check cannot reach its server in these tests, so it never grants Pro here.
''' </summary>
Public Class LicenceTests
    Inherits ProgramTest

    <Fact>
    Public Sub ActivationChecksEachFieldThenReportsTheUnreachableServerAndStaysFree()
        GlobalVariables.AllFeaturesFree = False
        Dim Window As Form1 = OpenForm()
        Window.Settings_Button.PerformClick()

        ' Fields are checked in order, email before key: the first row has a usable key but no
        ' email. Only a row that passes every check reaches the server.
        For Each Attempt In {("", "ABCDE-12345", "Please enter the email address used when purchasing Computer Game Booster Pro."),
                             ("player.example.com", "ABCDE-12345", "Please enter a valid email address."),
                             ("player@example.com", "ABCD", "Please enter your product key."),
                             ("player@example.com", "ABCDE-12345", "Computer Game Booster could not connect to the licence server.")}
            Window.Activation_Email_TextBox.Text = Attempt.Item1
            Window.Activation_Product_Key_TextBox.Text = Attempt.Item2

            Assert.Equal(Attempt.Item3, MessageShownBy(AddressOf Window.Activate_Pro_Button.PerformClick))
        Next

        ' The button is disabled while the server is tried and enabled again once that attempt
        ' ends.
        Assert.True(PumpUntil(Function() Window.Activate_Pro_Button.Enabled))
        Assert.False(GlobalVariables.GlobalActivatePro)
        Assert.Equal("Free Version", Window.Licence_Status_Label.Text)
        Assert.False(File.Exists(GlobalVariables.ComputerGameBoosterLicenceFile))
    End Sub

    <Fact>
    Public Sub ASavedLicenceIsCheckedAgainAtStartAndNotTrusted()
        GlobalVariables.AllFeaturesFree = False
        Directory.CreateDirectory(GlobalVariables.ComputerGameBoosterFolder)
        ' This licence file, in key=value lines, would make this a Pro start if it were trusted.
        File.WriteAllLines(GlobalVariables.ComputerGameBoosterLicenceFile, {"email=player@example.com", "product-key=ABCDE-12345", "product=Computer Game Booster Pro - Lifetime"})

        Dim Window As Form1 = OpenForm()

        Assert.False(GlobalVariables.GlobalActivatePro)
        Assert.Equal("Free Version", Window.Licence_Status_Label.Text)
    End Sub

    <Fact>
    Public Sub TheLicenceStateShowsInTheTopBarBadgesProOptionsAndSummary()
        ' Auto boosting is saved as on, so the summary reads ON whenever Pro is available.
        WriteSettings("auto-boost-games=True")

        For Each Pro As Boolean In {False, True}
            GlobalVariables.AllFeaturesFree = Pro
            Dim Window As Form1 = OpenForm()

            Assert.Equal(If(Pro, "Pro Version", "Free Version"), Window.Licence_Status_Label.Text)
            Assert.Equal(Pro, Window.Boost_Lower_Background_Priority_CheckBox.Enabled)
            Assert.Equal(Pro, Window.My_Games_Auto_Boost_CheckBox.Enabled)
            Assert.Equal(Not Pro, Window.Boost_Lower_Priority_Pro_Label.Visible)
            Assert.Equal(Not Pro, Window.Auto_Boost_Pro_Label.Visible)
            Assert.Equal(Not Pro, Window.Boost_Clear_RAM_Pro_Label.Visible)
            Assert.Equal(If(Pro, "Automatic boosting is ON", "Pro feature"), Window.Auto_Boost_Status_Label.Text)
            Window.My_Games_Button.PerformClick()
            Assert.Equal(Not Pro, Window.My_Games_Pro_Label.Visible)
            ' The window is closed so that the next pass opens a new one under the other licence
            ' state.
            Window.Close()
        Next
    End Sub

End Class
