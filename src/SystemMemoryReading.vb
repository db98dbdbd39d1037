''' <summary>
''' Holds one physical-memory snapshot: byte counts plus used and available shares as whole
''' percentages.
''' </summary>
Public Class SystemMemoryReading

    Public Property TotalBytes As ULong = 0
    Public Property UsedBytes As ULong = 0
    Public Property AvailableBytes As ULong = 0
    Public Property UsedPercentage As Integer = 0
    Public Property AvailablePercentage As Integer = 0

End Class
