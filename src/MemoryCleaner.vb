' Empties the working sets of other processes in the user's session, then of this process, and
' reports how far their resident memory dropped. GetEligibleProcesses filters the processes and
' snapshots the candidates. TrimProcessMemory sorts them largest first, trims all of them for Pro
' users or about half otherwise, and reads WorkingSet64 before and after each EmptyWorkingSet
' call. Processes that exit or throw are skipped without error.
Option Strict On
Option Explicit On

Imports System.Runtime.InteropServices

''' <summary>
''' ProcessesTrimmed counts only calls that returned True, so it can be lower than
''' ProcessesAttempted.
''' </summary>
Public Class MemoryCleanResult
    Public Property MemoryReleasedBytes As Long = 0
    Public Property ProcessesTrimmed As Integer = 0
    Public Property ProcessesAttempted As Integer = 0
    Public Property EligibleProcesses As Integer = 0
    Public Property IsProClean As Boolean = False

    ''' <summary>
    ''' Uses binary units, where 1073741824 is 1024^3 and 1048576 is 1024^2. For example, 1610612736
    ''' bytes shows "1.50 GB", 3145728 shows "3 MB" and 500000 shows "&lt; 1 MB".
    ''' </summary>
    Public ReadOnly Property MemoryReleasedText As String
        Get
            If MemoryReleasedBytes >= 1073741824L Then
                Return (MemoryReleasedBytes / 1073741824.0).ToString("0.00") & " GB"
            ElseIf MemoryReleasedBytes >= 1048576L Then
                Return (MemoryReleasedBytes / 1048576.0).ToString("0") & " MB"
            ElseIf MemoryReleasedBytes > 0 Then
                Return "< 1 MB"
            Else
                Return "0 MB"
            End If
        End Get
    End Property
End Class

Public Module MemoryCleaner
    ''' <summary>
    ''' Both callers treat a False return as nothing trimmed for that process.
    ''' </summary>
    <DllImport("psapi.dll", SetLastError:=True)>
    Private Function EmptyWorkingSet(ByVal ProcessHandle As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' Matched case-insensitively against Process.ProcessName, which carries no .exe suffix.
    ''' Processes listed here are never trimmed.
    ''' </summary>
    Private ReadOnly ExcludedProcessNames As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "System",
        "Idle",
        "Registry",
        "Secure System",
        "Memory Compression",
        "smss",
        "csrss",
        "wininit",
        "winlogon",
        "services",
        "lsass",
        "dwm",
        "explorer"
    }

    ''' <summary>
    ''' Snapshot of a candidate, so each Process object can be disposed during filtering. Only the
    ''' id is used later, to reopen the process.
    ''' </summary>
    Private Class MemoryProcessItem
        Public Property ProcessId As Integer = 0
        Public Property ProcessName As String = ""
        Public Property WorkingSetBytes As Long = 0
    End Class

    ''' <summary>
    ''' The current process is left out of the list and trimmed last. Its drop adds to
    ''' MemoryReleasedBytes but not to any process count.
    ''' </summary>
    Public Function TrimProcessMemory(ByVal UserHasPro As Boolean) As MemoryCleanResult
        Dim oResult As New MemoryCleanResult With {
            .IsProClean = UserHasPro
        }

        Dim oItems As List(Of MemoryProcessItem) = GetEligibleProcesses()
        oResult.EligibleProcesses = oItems.Count

        ' Largest first, so a non-Pro run covers the processes holding the most memory.
        oItems = oItems.OrderByDescending(Function(Item) Item.WorkingSetBytes).ToList()

        Dim intTargetCount As Integer = oItems.Count
        ' Non-Pro users get half the list rounded down, but at least one. For example, 7 eligible
        ' gives Floor(3.5) = 3, 1 gives Max(1, 0) = 1, and 0 stays 0 so the loop never runs.
        If Not UserHasPro AndAlso intTargetCount > 0 Then
            intTargetCount = CInt(Math.Max(1, Math.Floor(intTargetCount * 0.5)))
        End If

        ' The target count, even if some processes have exited since the snapshot.
        oResult.ProcessesAttempted = intTargetCount

        For i As Integer = 0 To intTargetCount - 1
            Dim oItem As MemoryProcessItem = oItems(i)

            Try
                ' The process may have exited since the snapshot. Any exception skips just that
                ' item.
                Using oProcess As Process = Process.GetProcessById(oItem.ProcessId)
                    oProcess.Refresh()

                    Dim lngBefore As Long = oProcess.WorkingSet64

                    If EmptyWorkingSet(oProcess.Handle) Then
                        ' Short pause, then Refresh, because Process keeps WorkingSet64 cached
                        ' until it is refreshed.
                        System.Threading.Thread.Sleep(10)

                        oProcess.Refresh()

                        Dim lngAfter As Long = oProcess.WorkingSet64
                        ' Clamped at zero so a process that grew meanwhile cannot lower the total.
                        oResult.MemoryReleasedBytes += Math.Max(0, lngBefore - lngAfter)
                        oResult.ProcessesTrimmed += 1
                    End If
                End Using
            Catch
            End Try
        Next

        oResult.MemoryReleasedBytes += TrimCurrentAppMemory()

        Return oResult
    End Function

    Private Function GetEligibleProcesses() As List(Of MemoryProcessItem)
        Dim oItems As New List(Of MemoryProcessItem)
        Dim intCurrentProcessId As Integer = Process.GetCurrentProcess.Id
        Dim intCurrentSessionId As Integer = Process.GetCurrentProcess.SessionId

        ' Each Process object is disposed in Finally whether it is kept, skipped or throws, since
        ' Continue For still runs Finally.
        For Each oProcess As Process In Process.GetProcesses()
            Try
                If oProcess.Id = intCurrentProcessId Then
                    Continue For
                End If

                If oProcess.SessionId <> intCurrentSessionId Then
                    Continue For
                End If

                If ExcludedProcessNames.Contains(oProcess.ProcessName) Then
                    Continue For
                End If

                oProcess.Refresh()

                Dim lngWorkingSet As Long = oProcess.WorkingSet64

                ' Processes under 5242880 bytes (5 MiB) are left out and do not count as eligible.
                If lngWorkingSet < 5242880L Then
                    Continue For
                End If

                oItems.Add(New MemoryProcessItem With {
                    .ProcessId = oProcess.Id,
                    .ProcessName = oProcess.ProcessName,
                    .WorkingSetBytes = lngWorkingSet
                })
            Catch
            Finally
                oProcess.Dispose()
            End Try
        Next

        Return oItems
    End Function

    Private Function TrimCurrentAppMemory() As Long
        Try
            Using oProcess As Process = Process.GetCurrentProcess()
                oProcess.Refresh()

                Dim lngBefore As Long = oProcess.WorkingSet64

                ' Collects, waits for finalizers, then collects again so objects released by
                ' finalizers are reclaimed before the working set is emptied.
                GC.Collect()
                GC.WaitForPendingFinalizers()
                GC.Collect()

                If Not EmptyWorkingSet(oProcess.Handle) Then
                    Return 0
                End If

                System.Threading.Thread.Sleep(10)
                oProcess.Refresh()

                Dim lngAfter As Long = oProcess.WorkingSet64
                Return Math.Max(0, lngBefore - lngAfter)
            End Using
        Catch
            Return 0
        End Try
    End Function

End Module
