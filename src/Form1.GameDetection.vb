' Watches for saved games to start and close, using a timer tick, and lets a tray menu item toggle
' the boost by hand. A busy flag keeps async ticks from overlapping. Each tick first honours an
' ignored process id. If the boost started automatically, the tick counts consecutive checks where
' the game is missing. Otherwise it starts the boost for the first saved game found running.
Partial Public Class Form1

    Private Async Sub Notify_Boost_ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Notify_Boost_ToolStripMenuItem.Click
        If GameBoostIsOn Then
            StopGameBoost(False)
        Else
            Await StartGameBoostAsync("", False)
        End If
    End Sub

    Private Async Sub Game_Detection_Timer_Tick(sender As Object, e As EventArgs) Handles Game_Detection_Timer.Tick
        ' The handler is Async, so a tick can fire while StartGameBoostAsync is still awaited;
        ' without this flag a second boost could start.
        If GameDetectionBusy Then Return
        If Not GlobalActivatePro OrElse Not AppSettings.AutoBoostGames Then Return
        GameDetectionBusy = True
        Try
            ' While this flag is set, nothing else runs until the recorded process id is gone, and
            ' then both values are reset.
            If IgnoreDetectedGameUntilClosed Then
                If IsProcessStillRunning(AutoDetectedProcessId) Then
                    Return
                Else
                    IgnoreDetectedGameUntilClosed = False
                    AutoDetectedProcessId = 0
                End If
            End If
            If GameBoostStartedAutomatically Then
                If IsGameStillRunning(DetectedGameProcessName) Then
                    GameMissingChecks = 0
                Else
                    GameMissingChecks += 1
                    ' The boost stops only after three ticks in a row without the game, and the
                    ' count resets whenever the game is seen. If RestoreWhenGameCloses is off, the
                    ' count keeps climbing and the boost stays on.
                    If GameMissingChecks >= 3 Then
                        If AppSettings.RestoreWhenGameCloses Then
                            GameMissingChecks = 0
                            StopGameBoost(True)
                        End If
                    End If
                End If
                ' This return means no other saved game is scanned while an automatic boost is
                ' active.
                Return
            End If
            If GameBoostIsOn Then Return
            For Each SelectedGame As SavedGame In AppSettings.Games
                Dim RunningGameProcess As Process = FindRunningProcess(SelectedGame.ProcessName)
                If Not RunningGameProcess Is Nothing Then
                    AutoDetectedProcessId = RunningGameProcess.Id
                    DetectedGameProcessName = RunningGameProcess.ProcessName
                    GameMissingChecks = 0
                    RunningGameProcess.Dispose()
                    Await StartGameBoostAsync(DetectedGameProcessName, True)
                    ' Only the first match, in AppSettings.Games order, is boosted.
                    Exit For
                End If
            Next
        Finally
            GameDetectionBusy = False
        End Try
    End Sub

    ''' <summary>
    ''' The first running process with that name, without ".exe", or Nothing. The caller disposes
    ''' what comes back.
    ''' </summary>
    Private Function FindRunningProcess(ByVal ProcessName As String) As Process
        If ProcessName = "" Then Return Nothing

        Dim RunningProcesses As Process() = Process.GetProcessesByName(ProcessName)
        If RunningProcesses.Length = 0 Then Return Nothing

        ' The loop starts at index 1, so only element 0 stays undisposed for the caller.
        For Index As Integer = 1 To RunningProcesses.Length - 1
            RunningProcesses(Index).Dispose()
        Next

        Return RunningProcesses(0)
    End Function

    Private Function IsGameStillRunning(ByVal ProcessName As String) As Boolean
        Using RunningGameProcess As Process = FindRunningProcess(ProcessName)
            Return RunningGameProcess IsNot Nothing
        End Using
    End Function

    ''' <summary>
    ''' An Id of 0, or one whose process has gone, gives False.
    ''' </summary>
    Private Function IsProcessStillRunning(ByVal ProcessId As Integer) As Boolean
        If ProcessId = 0 Then Return False

        Try
            Using RunningProcess As Process = Process.GetProcessById(ProcessId)
                Return Not RunningProcess.HasExited
            End Using
        Catch
            Return False
        End Try
    End Function

End Class
