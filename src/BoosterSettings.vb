Imports System.IO

''' <summary>
''' The user's choices and saved games, kept in GlobalVariables.ComputerGameBoosterSettingsFile as
''' one key=value per line, with a game= line for each saved game's path.
''' </summary>
Public Class BoosterSettings

    Public Property ClearMemory As Boolean = True
    Public Property UseHighPerformancePowerPlan As Boolean = True
    Public Property EnableWindowsGameMode As Boolean = True
    Public Property LowerBackgroundPriorities As Boolean = False
    Public Property AutoBoostGames As Boolean = False
    Public Property RestoreWhenGameCloses As Boolean = True
    Public Property ShowNotifications As Boolean = True
    Public Property MinimiseToTray As Boolean = False
    Public Property StartMinimised As Boolean = False
    Public Property Games As New List(Of SavedGame)

    ''' <summary>
    ''' A missing file, an unknown key or a value that is not True or False leaves the default in
    ''' place, and an unreadable file is passed over, so loading never throws.
    ''' </summary>
    Public Sub Load()
        Try
            If Not File.Exists(GlobalVariables.ComputerGameBoosterSettingsFile) Then Return

            For Each Line As String In File.ReadAllLines(GlobalVariables.ComputerGameBoosterSettingsFile)
                Dim SplitAt As Integer = Line.IndexOf("="c)
                If SplitAt < 1 Then Continue For

                Dim Key As String = Line.Substring(0, SplitAt).Trim().ToLowerInvariant()
                Dim Value As String = Line.Substring(SplitAt + 1).Trim()
                Dim Flag As Boolean

                If Key = "game" Then
                    If Value <> "" Then Games.Add(New SavedGame With {.ExePath = Value})
                ElseIf Boolean.TryParse(Value, Flag) Then
                    Select Case Key
                        Case "clear-memory" : ClearMemory = Flag
                        Case "high-performance-power-plan" : UseHighPerformancePowerPlan = Flag
                        Case "windows-game-mode" : EnableWindowsGameMode = Flag
                        Case "lower-background-priorities" : LowerBackgroundPriorities = Flag
                        Case "auto-boost-games" : AutoBoostGames = Flag
                        Case "restore-when-game-closes" : RestoreWhenGameCloses = Flag
                        Case "show-notifications" : ShowNotifications = Flag
                        Case "minimise-to-tray" : MinimiseToTray = Flag
                        Case "start-minimised" : StartMinimised = Flag
                    End Select
                End If
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Overwrites the whole file, as LicenceManager does with the licence file.
    ''' </summary>
    Public Sub Save()
        Directory.CreateDirectory(GlobalVariables.ComputerGameBoosterFolder)
        Using Writer As New StreamWriter(GlobalVariables.ComputerGameBoosterSettingsFile, False)
            Writer.WriteLine("clear-memory=" & ClearMemory)
            Writer.WriteLine("high-performance-power-plan=" & UseHighPerformancePowerPlan)
            Writer.WriteLine("windows-game-mode=" & EnableWindowsGameMode)
            Writer.WriteLine("lower-background-priorities=" & LowerBackgroundPriorities)
            Writer.WriteLine("auto-boost-games=" & AutoBoostGames)
            Writer.WriteLine("restore-when-game-closes=" & RestoreWhenGameCloses)
            Writer.WriteLine("show-notifications=" & ShowNotifications)
            Writer.WriteLine("minimise-to-tray=" & MinimiseToTray)
            Writer.WriteLine("start-minimised=" & StartMinimised)

            For Each Game As SavedGame In Games
                Writer.WriteLine("game=" & Game.ExePath)
            Next
        End Using
    End Sub

End Class
