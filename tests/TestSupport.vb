Imports System.Reflection
Imports Microsoft.Win32

' Form1 and the modules share state and one display, so the tests run one at a time, all on one
' thread.
<Assembly: CollectionBehavior(DisableTestParallelization:=True, MaxParallelThreads:=1)>

''' <summary>
''' Each test starts from no settings, no licence, no registry values, the Balanced power plan and
''' no boost, with the stand-ins from stubs/ on PATH ahead of a test explorer.exe that logs what it
''' is asked to open. It drives Form1 as a user would, pumping its messages on the test's thread.
''' </summary>
Public MustInherit Class ProgramTest
    Implements IDisposable

    Protected Shared ReadOnly TestFolder As String = Environment.GetEnvironmentVariable("HOME")
    Protected Shared ReadOnly ExplorerLog As String = Path.Combine(TestFolder, "explorer.log")
    Private Shared ReadOnly TestBinFolder As String = Path.Combine(TestFolder, "bin")

    Private ReadOnly OpenedForms As New List(Of Form1)
    Private ReadOnly StartedProcesses As New List(Of Process)

    Shared Sub New()
        ' Mono's file dialog opens on the last folder that this file names, which may be an earlier
        ' run's deleted checkout; without it, each run's dialog starts as a first run's does.
        File.Delete(Path.Combine(TestFolder, ".mono", "mwf_config"))
        Directory.CreateDirectory(TestBinFolder)
        Dim FakeExplorer As String = Path.Combine(TestBinFolder, "explorer.exe")
        File.WriteAllText(FakeExplorer, "#!/bin/sh" & vbLf & "echo ""$*"" >> """ & ExplorerLog & """" & vbLf)
        Process.Start("chmod", "+x """ & FakeExplorer & """").WaitForExit()

        Dim StubsFolder As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs"))
        Environment.SetEnvironmentVariable("PATH", TestBinFolder & ":" & StubsFolder & ":" & Environment.GetEnvironmentVariable("PATH"))
    End Sub

    Protected Sub New()
        For Each Folder As String In {GlobalVariables.ComputerGameBoosterFolder, Path.Combine(Environment.GetEnvironmentVariable("XDG_DATA_HOME"), "powercfg")}
            If Directory.Exists(Folder) Then Directory.Delete(Folder, True)
        Next
        File.Delete(ExplorerLog)
        Registry.CurrentUser.DeleteSubKeyTree("Software\Microsoft", False)

        GlobalVariables.AllFeaturesFree = True
        GlobalVariables.GlobalActivatePro = False
        GlobalVariables.GameBoostIsOn = False
        GlobalVariables.GameBoostStartedAutomatically = False
        GlobalVariables.DetectedGameProcessName = ""
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each OpenedForm As Form1 In OpenedForms
            If Not OpenedForm.IsDisposed Then OpenedForm.Close()
        Next

        GameBoosterManager.StopGameBoost()

        ' Mono's finalizers free the closed forms' fonts and regions through libgdiplus, which is
        ' not safe beside painting on this thread: they are run here, while nothing paints.
        GC.Collect()
        GC.WaitForPendingFinalizers()

        For Each StartedProcess As Process In StartedProcesses
            If Not StartedProcess.HasExited Then StartedProcess.Kill()
            StartedProcess.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Creates and shows Form1 as the program does, and returns once Form1_Load has finished.
    ''' </summary>
    Protected Function OpenForm() As Form1
        Dim Opened As New Form1()
        OpenedForms.Add(Opened)
        Opened.Show()
        Assert.True(PumpUntil(Function() Not GlobalVariables.AppIsLoading))
        Return Opened
    End Function

    Protected Shared Function PumpUntil(Condition As Func(Of Boolean), Optional Seconds As Double = 15) As Boolean
        Dim Deadline As DateTime = DateTime.Now.AddSeconds(Seconds)

        Do
            Application.DoEvents()
            If Condition() Then Return True
            Threading.Thread.Sleep(20)
        Loop While DateTime.Now < Deadline

        Return False
    End Function

    ''' <summary>
    ''' Raises an event through its protected On method, as the timer, mouse or click would.
    ''' </summary>
    Protected Shared Sub Raise(Target As Object, OnMethodName As String, Args As EventArgs)
        Target.GetType().GetMethod(OnMethodName, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {Args.GetType()}, Nothing).Invoke(Target, {Args})
    End Sub

    ''' <summary>
    ''' Waits for a task of the program's while pumping the messages its awaits continue on.
    ''' </summary>
    Protected Shared Function Finish(Of T)(Work As Task(Of T)) As T
        Assert.True(PumpUntil(Function() Work.IsCompleted))
        Return Work.Result
    End Function

    ''' <summary>
    ''' Runs the action, closes the first message box it shows (at once or after an await) and
    ''' returns that box's text, or Nothing when none came.
    ''' </summary>
    Protected Shared Function MessageShownBy(Action As Action) As String
        Dim Shown As String = Nothing

        Using Watcher As New Timer With {.Interval = 50}
            AddHandler Watcher.Tick, Sub()
                                         Dim Box As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(OpenForm) OpenForm.GetType().Name = "MessageBoxForm")
                                         If Box Is Nothing OrElse Shown IsNot Nothing Then Return
                                         Shown = CStr(Box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Box))
                                         Box.Close()
                                     End Sub
            Watcher.Start()
            Action()
            PumpUntil(Function() Shown IsNot Nothing, 5)
        End Using

        Return Shown
    End Function

    ''' <summary>
    ''' Runs the action and, once it opens the file dialog, types the path and presses Open.
    ''' </summary>
    Protected Shared Sub ChooseFile(Dialog As FileDialog, FilePath As String, Action As Action)
        Dim Field As Func(Of String, Object) = Function(Name) GetType(FileDialog).GetField(Name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Dialog)

        Using Watcher As New Timer With {.Interval = 50}
            AddHandler Watcher.Tick, Sub()
                                         Dim DialogForm As Form = CType(Field("form"), Form)
                                         If DialogForm Is Nothing OrElse Not DialogForm.Visible Then Return
                                         Watcher.Stop()
                                         CType(Field("fileNameComboBox"), ComboBox).Text = FilePath
                                         CType(Field("openSaveButton"), Button).PerformClick()
                                     End Sub
            Watcher.Start()
            Action()
        End Using
    End Sub

    ''' <summary>
    ''' A native program copied under a game's name, so its process is named like the game.
    ''' </summary>
    Protected Shared Function GamePath(Name As String) As String
        Dim GameFile As String = Path.Combine(TestFolder, "games", Name & ".exe")

        If Not File.Exists(GameFile) Then
            Directory.CreateDirectory(Path.GetDirectoryName(GameFile))
            File.Copy("/bin/sleep", GameFile)
        End If

        Return GameFile
    End Function

    Protected Function StartProcess(FilePath As String) As Process
        Dim Started As Process = Process.Start(New ProcessStartInfo(FilePath, "600") With {.UseShellExecute = False})
        StartedProcesses.Add(Started)
        Return Started
    End Function

    Protected Shared Sub WriteSettings(ParamArray Lines As String())
        Directory.CreateDirectory(GlobalVariables.ComputerGameBoosterFolder)
        File.WriteAllLines(GlobalVariables.ComputerGameBoosterSettingsFile, Lines)
    End Sub

    Protected Shared Function SavedSettings() As String()
        Return File.ReadAllLines(GlobalVariables.ComputerGameBoosterSettingsFile)
    End Function

    Protected Shared Function RegistryValue(KeyPath As String, ValueName As String) As Object
        Using ValueKey As RegistryKey = Registry.CurrentUser.OpenSubKey(KeyPath)
            Return ValueKey?.GetValue(ValueName)
        End Using
    End Function

    Protected Shared Function GameModeValue() As Object
        Return RegistryValue("Software\Microsoft\GameBar", "AutoGameModeEnabled")
    End Function

End Class
