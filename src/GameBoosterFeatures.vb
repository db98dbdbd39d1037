' Lowers Normal-priority processes in the current session to BelowNormal during a boost and later
' puts them back. LowerBackgroundPriorities records each original priority class by process ID in
' OriginalPriorities, which RestoreBackgroundPriorities reads and then empties. Because lowering
' first clears that record, a second lowering before a restore discards the earlier originals.
Imports System.Diagnostics
Public Module GameBoosterFeatures

    ''' <summary>
    ''' Holds the class seen before lowering for every process that passes the filters, including
    ''' processes left alone because they were not Normal.
    ''' </summary>
    Private OriginalPriorities As New Dictionary(Of Integer, ProcessPriorityClass)

    Public Function LowerBackgroundPriorities(Optional GameProcessName As String = "") As Integer

        Dim ProcessesChanged As Integer = 0

        Try
            OriginalPriorities.Clear()

            Dim CurrentProcess As Process = Process.GetCurrentProcess()
            Dim CurrentSessionId As Integer = CurrentProcess.SessionId

            ' Matched without ".exe" and ignoring case, because Process.ProcessName carries no
            ' extension.
            Dim ProtectedProcesses As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
                "system",
                "idle",
                "registry",
                "smss",
                "csrss",
                "wininit",
                "winlogon",
                "services",
                "lsass",
                "svchost",
                "dwm",
                "fontdrvhost",
                "audiodg",
                "explorer"
            }

            ' Any process that throws, for example when its priority cannot be read, is skipped
            ' and counted nowhere. Each Process object is disposed in Finally.
            For Each AppProcess As Process In Process.GetProcesses()
                Try

                    If AppProcess.Id = CurrentProcess.Id Then
                        Continue For
                    End If

                    If AppProcess.SessionId <> CurrentSessionId Then
                        Continue For
                    End If

                    If ProtectedProcesses.Contains(AppProcess.ProcessName) Then
                        Continue For
                    End If

                    ' The game is exempted by name, so "Game.exe" becomes "Game" and matches a
                    ' process named "game".
                    If GameProcessName <> "" AndAlso
                       AppProcess.ProcessName.Equals(GameProcessName.Replace(".exe", ""),
                                                    StringComparison.OrdinalIgnoreCase) Then
                        Continue For
                    End If

                    If OriginalPriorities.ContainsKey(AppProcess.Id) = False Then
                        OriginalPriorities.Add(AppProcess.Id, AppProcess.PriorityClass)
                    End If

                    ' Only Normal is lowered. Processes of any other class keep that class and are
                    ' not counted.
                    If AppProcess.PriorityClass = ProcessPriorityClass.Normal Then
                        AppProcess.PriorityClass = ProcessPriorityClass.BelowNormal
                        ProcessesChanged += 1
                    End If

                Catch
                Finally
                    AppProcess.Dispose()
                End Try
            Next

        Catch

        End Try

        ' Returns the number of processes actually moved to BelowNormal, or 0 if listing the
        ' processes fails.
        Return ProcessesChanged

    End Function

    ''' <summary>
    ''' Processes that have exited or can no longer be opened are skipped. The record is emptied in
    ''' Finally, so a second call does nothing.
    ''' </summary>
    Public Sub RestoreBackgroundPriorities()

        Try

            For Each ChangedApp In OriginalPriorities

                Try

                    Using AppProcess As Process = Process.GetProcessById(ChangedApp.Key)

                        If AppProcess.HasExited = False Then
                            AppProcess.PriorityClass = ChangedApp.Value
                        End If

                    End Using

                Catch
                End Try

            Next

        Catch
        Finally
            OriginalPriorities.Clear()
        End Try

    End Sub

End Module
