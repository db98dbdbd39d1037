' Switches the active Windows power plan to the high-performance scheme through powercfg.exe, and
' later reactivates the plan that was active before. Two module fields carry state between calls:
' the saved plan GUID and a flag. Enabling sets both only after the switch succeeds. Restoring
' clears them only after the old plan is back, so a failed restore can be retried. Both the plan
' name and the GUID are parsed from the output of /getactivescheme.
Imports System.Diagnostics
Imports System.Text.RegularExpressions

Public Module PowerPlanManager

    Private OriginalPowerPlanGuid As String = ""
    Private PowerPlanChanged As Boolean = False

    ' High performance power plan management via powercfg.exe
    Public Function EnableHighPerformancePowerPlan() As Boolean

        ' While an earlier switch is still unrestored, the plan saved before it stays the original.
        If PowerPlanChanged = True Then Return RunPowerCfg("/setactive SCHEME_MIN")

        ' The current GUID is read before switching. If it cannot be parsed, nothing is changed
        ' and False is returned.
        OriginalPowerPlanGuid = GetActivePowerPlanGuid()
        If OriginalPowerPlanGuid = "" Then Return False

        If RunPowerCfg("/setactive SCHEME_MIN") = False Then
            ' Clears the saved GUID so a failed switch leaves no restore pending.
            OriginalPowerPlanGuid = ""
            Return False
        End If

        PowerPlanChanged = True
        Return True

    End Function

    Public Function RestoreOriginalPowerPlan() As Boolean

        ' Returns True when there is nothing to undo, so calling it without a prior enable, or
        ' calling it twice, does nothing.
        If PowerPlanChanged = False OrElse OriginalPowerPlanGuid = "" Then Return True

        ' On failure both fields are kept, so a later call tries the same GUID again.
        Dim bSuccess = RunPowerCfg("/setactive " & OriginalPowerPlanGuid)
        If bSuccess = True Then
            PowerPlanChanged = False
            OriginalPowerPlanGuid = ""
        End If

        Return bSuccess

    End Function

    Public Function GetActivePowerPlanName() As String

        Try
            Dim Output As String = RunPowerCfgAndReadOutput("/getactivescheme")
            ' The lazy group stops at the first closing bracket, so output ending "(Balanced)"
            ' yields "Balanced".
            Dim Match As Match = Regex.Match(Output, "\((.*?)\)")
            If Match.Success Then Return Match.Groups(1).Value.Trim
        Catch
        End Try

        Return "Windows default"

    End Function

    Private Function GetActivePowerPlanGuid() As String

        Try
            Dim OutputLine As String = RunPowerCfgAndReadOutput("/getactivescheme")
            ' Takes the first 36-character run of hex digits and hyphens, the length of a GUID
            ' written 8-4-4-4-12. Hyphen positions are not checked.
            Dim Guid As Match = Regex.Match(OutputLine, "[A-Fa-f0-9\-]{36}")
            If Guid.Success Then Return Guid.Value
        Catch
        End Try

        Return ""

    End Function

    Private Function RunPowerCfg(ByVal Arguments As String) As Boolean

        Try
            Using Proc As New Process
                Proc.StartInfo = New ProcessStartInfo("powercfg.exe", Arguments)
                Proc.StartInfo.UseShellExecute = False
                Proc.StartInfo.CreateNoWindow = True
                Proc.Start()
                ' If powercfg is still running after 10 seconds, HasExited is False and the call
                ' reports failure without reading ExitCode.
                Proc.WaitForExit(10000)
                Return Proc.HasExited AndAlso Proc.ExitCode = 0
            End Using
        Catch
            Return False
        End Try

    End Function

    Private Function RunPowerCfgAndReadOutput(ByVal Arguments As String) As String

        Using Proc As Process = New Process
            Proc.StartInfo = New ProcessStartInfo("powercfg.exe", Arguments)
            Proc.StartInfo.UseShellExecute = False
            Proc.StartInfo.RedirectStandardOutput = True
            Proc.StartInfo.CreateNoWindow = True
            Proc.Start()
            ' Output is read to the end before waiting, so ReadToEnd blocks until the stream
            ' closes and is not bounded by the timeout. Exceptions here reach the callers, which
            ' catch them.
            Dim Output As String = Proc.StandardOutput.ReadToEnd()
            Proc.WaitForExit(10000)
            Return Output
        End Using

    End Function

End Module
