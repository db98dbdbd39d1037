' Samples total CPU load through a performance counter and physical memory through ComputerInfo.
' Initialise must run before GetCpuUsage, which otherwise returns 0, and Close disposes the
' counter. On failure these methods return 0 or a zeroed reading instead of throwing.
Imports System.Diagnostics

Public Class SystemMonitorManager

    Private CpuUsageCounter As PerformanceCounter

    Public Sub Initialise()

        Try
            CpuUsageCounter = New PerformanceCounter("Processor", "% Processor Time", "_Total")
            ' The first NextValue of a rate counter returns 0, so it is primed here. The next call
            ' then reports load over the interval since this one.
            CpuUsageCounter.NextValue()
        Catch
            CpuUsageCounter = Nothing
        End Try

    End Sub

    Public Function GetCpuUsage() As Integer

        Try
            If CpuUsageCounter Is Nothing Then Return 0
            ' CInt rounds to the nearest whole number, and the result is clamped to 0–100.
            Dim Value As Integer = CInt(CpuUsageCounter.NextValue)
            Return Math.Max(0, Math.Min(100, Value))
        Catch
            Return 0
        End Try

    End Function

    Public Function GetMemoryReading() As SystemMemoryReading

        Dim Reading As New SystemMemoryReading

        Try
            Dim Info As New Microsoft.VisualBasic.Devices.ComputerInfo

            Reading.TotalBytes = Info.TotalPhysicalMemory
            Reading.AvailableBytes = Info.AvailablePhysicalMemory

            ' A zero total leaves the used bytes and both percentages at 0, avoiding division by
            ' zero.
            If Reading.TotalBytes = 0 Then Return Reading

            Reading.UsedBytes = Reading.TotalBytes - Reading.AvailableBytes
            ' The / operator yields a Double, so the ratio is not truncated. With 16 GiB total and
            ' 4 GiB available, used is 12 GiB, giving 75 and 25.
            Reading.UsedPercentage = CInt((Reading.UsedBytes / Reading.TotalBytes) * 100)
            Reading.AvailablePercentage = CInt((Reading.AvailableBytes / Reading.TotalBytes) * 100)
            Reading.UsedPercentage = Math.Max(0, Math.Min(100, Reading.UsedPercentage))
            Reading.AvailablePercentage = Math.Max(0, Math.Min(100, Reading.AvailablePercentage))

        Catch
        End Try

        Return Reading

    End Function

    Public Sub Close()

        Try
            If CpuUsageCounter IsNot Nothing Then CpuUsageCounter.Dispose()
        Catch
        End Try

    End Sub

End Class
