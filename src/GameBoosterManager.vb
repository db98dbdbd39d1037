''' <summary>
''' Starts and stops a Game Boost, with the private BoosterActive flag recording whether one is
''' running. A second start is refused, and a stop while inactive reports success without changing
''' anything. StartGameBoostAsync fails when no option is selected, counting priorities only with
''' UserHasPro; it then applies power plan, Game Mode, priorities and memory trimming in that order,
''' running the trim on a thread-pool task. Power plan and Game Mode add to ActionsApplied only when
''' their call returns True, while priorities and trimming always add one. StopGameBoost reverses
''' priorities, power plan and Game Mode.
''' </summary>
Public Module GameBoosterManager

    Private BoosterActive As Boolean = False

    Public Function StopGameBoost() As GameBoostResult

        Dim Result As New GameBoostResult

        If BoosterActive = False Then
            Result.Success = True
            Result.Message = "Game Boost is already turned off."
            Return Result
        End If

        RestoreBackgroundPriorities()
        RestoreOriginalPowerPlan()
        RestoreWindowsGameMode()

        BoosterActive = False

        Result.Success = True
        Result.Message = "Your original Windows settings were restored."
        Return Result

    End Function

    Public Async Function StartGameBoostAsync(Settings As BoosterSettings, UserHasPro As Boolean, Optional GameProcessName As String = "") As Task(Of GameBoostResult)

        Dim Result As New GameBoostResult

        If BoosterActive = True Then
            Result.Message = "Game Boost is already running."
            Return Result
        End If

        Dim SelectedActionCount As Integer = 0

        If Settings.ClearMemory = True Then SelectedActionCount += 1
        If Settings.UseHighPerformancePowerPlan = True Then SelectedActionCount += 1
        If Settings.EnableWindowsGameMode = True Then SelectedActionCount += 1
        If Settings.LowerBackgroundPriorities = True AndAlso UserHasPro = True Then SelectedActionCount += 1

        If SelectedActionCount = 0 Then
            Result.Message = "Select at least one Game Boost option."
            Return Result
        End If

        If Settings.UseHighPerformancePowerPlan = True Then
            If EnableHighPerformancePowerPlan() = True Then Result.ActionsApplied += 1
        End If

        If Settings.EnableWindowsGameMode = True Then
            If EnableWindowsGameMode() = True Then Result.ActionsApplied += 1
        End If

        If Settings.LowerBackgroundPriorities = True AndAlso UserHasPro = True Then
            Result.BackgroundPrioritiesLowered = LowerBackgroundPriorities(GameProcessName)
            Result.ActionsApplied += 1
        End If

        If Settings.ClearMemory = True Then

            Dim CleanResult As MemoryCleanResult = Await Task.Run(
                Function()
                    Return TrimProcessMemory(UserHasPro)
                End Function)

            Result.MemoryReleasedText = CleanResult.MemoryReleasedText
            Result.ProcessesOptimised = CleanResult.ProcessesTrimmed
            Result.ActionsApplied += 1

        End If

        BoosterActive = True

        Result.Success = True
        Result.Message = "Game Boost completed successfully."
        Return Result

    End Function

End Module
